' Shows a dialog that lets the user open the printer form (frm_Impresoras) or leave, and reports
' the choice through DialogResult: OK after the printer form, Abort on exit. Callers get it
' through Instance, which keeps one shared form. Both buttons clear that shared reference before
' closing, so the next call builds a new form. Both constructors set the database and utility
' objects, then call lanzarPrincipal to build and style the controls.
Imports Redimensionar
Public Class frmAvisoImpresora

    Private Shared singleInstance As frmAvisoImpresora
    Private con As OleDb.OleDbConnection
    Private disco_num, procesador, Idterminal, tipo_programa As String
    Private colorMarcoBoton, colorletralabel As Color
    Private bd As ConexionBD.ConexionBD
    Private ut As Utilidades.Utilidades1

    ''' <summary>
    ''' If the form already exists it is only activated, and the _bd and _ut arguments are ignored.
    ''' </summary>
    Public Shared ReadOnly Property Instance(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1) As frmAvisoImpresora
        Get
            If (singleInstance Is Nothing) Then
                singleInstance = New frmAvisoImpresora(_bd, _ut)

            Else
                singleInstance.Activate()
            End If
            Return singleInstance
        End Get
    End Property
    Public Sub New(ByVal _bd As ConexionBD.ConexionBD, ByVal _ut As Utilidades.Utilidades1)


        ' Idterminal joins the disk number and processor values, e.g. "A1" and "B2" give "A1B2".
        bd = _bd : ut = _ut : disco_num = ut.disco_num : procesador = ut.proc : Idterminal = disco_num & procesador
        lanzarPrincipal()
    End Sub
    ''' <summary>
    ''' Opens its own connection and builds Utilidades1 from it with empty strings and the startup
    ''' path.
    ''' </summary>
    Public Sub New()
        bd = ConexionBD.ConexionBD.AbrirConexion()
        ut = New Utilidades.Utilidades1(bd.conexion, "", "", "", Application.StartupPath)
        disco_num = ut.disco_num : procesador = ut.proc : Idterminal = ut.disco_num & ut.proc
        lanzarPrincipal()
    End Sub
    Public Sub lanzarPrincipal()
        InitializeComponent()
        colorletralabel = Color.Black
        ' Reads the exit button's designer border color before Colorear restyles the form.
        colorMarcoBoton = cmd_Salir.FlatAppearance.BorderColor
        Dim clrs As New Colorear(bd.conexion, ut.disco_num, ut.proc)
        clrs.ColorearFormulario(Me)
        ' Label text stays black unless the connection string contains "Ax6BD" (case-sensitive) or
        ' "SELTEVIK" (any case).
        If bd.conexion.ConnectionString.Contains("Ax6BD") = True Then colorletralabel = clrs.Obtenercolorletra() Else If UCase(bd.conexion.ConnectionString).Contains("SELTEVIK") = True Then colorletralabel = clrs.Obtenercolorletra()

        Dim redimi As New Redimensionar.Redimensionar()
        ' Scales the form from its design size to the primary screen's working area.
        redimi.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)


    End Sub


    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim p As New frm_Impresoras(bd, ut.disco_num, ut.proc)
        p.ShowDialog()
        ' A form shown with ShowDialog is not disposed on close, so it is released here.
        p.Dispose()
        DialogResult = Windows.Forms.DialogResult.OK : singleInstance = Nothing : Me.Close()

    End Sub

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click
        DialogResult = Windows.Forms.DialogResult.Abort : singleInstance = Nothing : Me.Close()
    End Sub


End Class
