''' <summary>
''' Lets the user set or clear a logo image on a form that is scaled to the primary screen and
''' coloured from the database connection. The constructor stores the connection and utilities,
''' resizes the form, derives a mode string from the connection string, colours the form, runs the
''' touch check and wires the save button. Choosing a file or resetting to the built-in picture
''' records the choice in the picture's Tag and reveals the save button. On load, the two panels are
''' stacked below the header panel.
''' </summary>
Public Class frmDisEmail

    Dim _bd As ConexionBD.ConexionBD
    Dim _com As String = "windows"
    Dim _Colorear As Redimensionar.Colorear
    Dim _Utilidades As Utilidades.Utilidades1
    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1)
        Me._bd = _bd
        Me._Utilidades = _ut
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

        Dim _Redimensionar As Redimensionar.Redimensionar = New Redimensionar.Redimensionar
        _Redimensionar.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)
        ' Both checks run in turn, so a connection string containing both "POSTGRES" and "MYSQL"
        ' ends as "linux"; UCase makes the match case-insensitive.
        If UCase(_bd.conexion.ConnectionString).Contains("POSTGRES") Then
            Me._com = "windowsWPF"
        End If
        If UCase(_bd.conexion.ConnectionString).Contains("MYSQL") Then
            Me._com = "linux"
        End If
        Me._Colorear = New Redimensionar.Colorear(Me._bd.conexion, _Utilidades.disco_num, _Utilidades.proc)
        Me._Colorear.ColorearFormulario(Me)
        Me.ComprobarTactil()
        AddHandler Me.cmdGuardar.Click, AddressOf Me.cmdGuardar_Click
    End Sub

    Private Sub cmdNoImagen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNoImagen.Click
        Me.picLogoSolver.Image = My.Resources.fondoPerfil
        ' An empty Tag marks that no file is chosen, as opposed to the file path stored when an
        ' image is picked.
        Me.picLogoSolver.Tag = ""
        Me.cmdGuardar.Visible = True
    End Sub

    Private Sub cmdImgDefecto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImgDefecto.Click
        Me.SeleccionarImagen()
    End Sub

    Private Sub SeleccionarImagen()
        Dim dlgAbrir As OpenFileDialog = New OpenFileDialog
        dlgAbrir.Title = ""
        dlgAbrir.InitialDirectory = Application.StartupPath & ""
        dlgAbrir.Filter = ""
        dlgAbrir.FilterIndex = 1
        dlgAbrir.RestoreDirectory = True
        If dlgAbrir.ShowDialog() = DialogResult.OK Then
            Dim fichero As String = dlgAbrir.FileName
            ' Guards against an empty file name so that neither Tag nor the picture changes.
            If fichero.Length > 0 Then
                ' The path is kept in Tag because the loaded Image itself does not carry the
                ' file's location.
                Me.picLogoSolver.Tag = fichero
                Me.picLogoSolver.Load(fichero)
                Me.cmdGuardar.Visible = True
            End If
        End If
    End Sub

    Private Sub cmdSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSalir.Click
        Me.Close()
    End Sub

    Private Sub frmDisEmail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' For example, with Panel1 50 high and frConfiguracion1 200 high, frConfiguracion1 goes to
        ' 66 and Panel2 to 270.
        Me.frConfiguracion1.Top = Me.Panel1.Height + 16
        Me.Panel2.Top = Me.Panel1.Height + Me.frConfiguracion1.Height + 20
    End Sub

End Class
