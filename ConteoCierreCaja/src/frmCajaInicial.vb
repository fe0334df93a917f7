' Shows a modal dialog that asks for an opening cash amount and gives it back to the caller in
' campoSalida with DialogResult OK, or with Cancel from the exit button. The constructor stores
' the connection and utility values first, then calls lanzarPrincipal. That method builds the
' controls, rescales the form to the primary screen's working area and colors it through the
' shared connection. Key presses in the text box are filtered against the configured decimal
' count, and Enter runs the accept handler.
Imports ConexionBD.ConexionBD
Imports Comprobaciones.Comprobaciones
Imports Redimensionar.Redimensionar
Imports Utilidades.Utilidades1
Imports System.Data.OleDb

Public Class frmCajaInicial
    Private bd_conteo As System.Data.OleDb.OleDbConnection
    Private bd_productos As System.Data.OleDb.OleDbConnection

    Private ventana As Redimensionar.Redimensionar

    Private obtencioncolor As Redimensionar.Colorear

    Private disco_num As String
    Private proc As String
    Private campo As Double
    Private catidad As Double
    Private pr_codigo As String
    Private ENLACE As String

    Private cArchivos As String

    'objeto para obtener los colores empleados para el diseño
    Private COLORfondoFOCOcajas As System.Drawing.Color

    Private COLORfondoNOFOCOcajas As System.Drawing.Color

    Private ConexionDB As ConexionBD.ConexionBD

    Dim bdUtili As Utilidades.Utilidades1

    Dim totalDecimales As Integer

    ''' <summary>
    ''' Fields must be assigned before lanzarPrincipal runs, because Colorear is built from
    ''' bd_conteo, disco_num and proc.
    ''' </summary>
    Sub New(_bd As ConexionBD.ConexionBD, _ut As Utilidades.Utilidades1, _numdecimales As Integer)

        ConexionDB = _bd

        bdUtili = _ut

        bd_conteo = ConexionDB.conexion
        disco_num = _ut.disco_num
        proc = _ut.proc
        ENLACE = disco_num + proc

        totalDecimales = _numdecimales

        lanzarPrincipal()

    End Sub

    Public Sub lanzarPrincipal()

        InitializeComponent()

        ventana = New Redimensionar.Redimensionar
        ventana.CambiarTamaño(Me, Me.Width, Me.Height, Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

        obtencioncolor = New Redimensionar.Colorear(bd_conteo, disco_num, proc)

        obtencioncolor.ColorearFormulario(Me)

        ' The provider is picked by a lowercase substring of the connection string. Jet and the
        ' SQL providers set both color fields, while ACE and any other provider leave them at
        ' their default value.
        If LCase(ConexionDB.conexion.ConnectionString).Contains("microsoft.jet.oledb.4.0") Then

            COLORfondoNOFOCOcajas = obtencioncolor.Obtenercolorletra
            COLORfondoFOCOcajas = (cmd_Salir.FlatAppearance.BorderColor)

        ElseIf LCase(ConexionDB.conexion.ConnectionString).Contains("microsoft.ace.oledb.12.0") Then

        ElseIf LCase(ConexionDB.conexion.ConnectionString).Contains("sqloledb.1") Or LCase(ConexionDB.conexion.ConnectionString).Contains("sqlncli10") Then

            COLORfondoNOFOCOcajas = obtencioncolor.Obtenercolorletra
            COLORfondoFOCOcajas = (cmd_Salir.FlatAppearance.BorderColor)

        End If

    End Sub

    ''' <summary>
    ''' Set only when the amount is accepted, so the caller should read it only after DialogResult
    ''' OK.
    ''' </summary>
    Public campoSalida As Double

    Private Sub cmd_Salir_Click(sender As Object, e As EventArgs) Handles cmd_Salir.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub txtCajaInicial_GotFocus(sender As Object, e As EventArgs) Handles txtCajaInicial.GotFocus

        ' Selecting all lets new typing replace the previous amount instead of appending to it.
        txtCajaInicial.BackColor = obtencioncolor.ObtenerColor_Foco

        txtCajaInicial.SelectAll()

    End Sub

    Private Sub txtCajaInicial_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCajaInicial.KeyPress

        ' Enter calls the accept handler directly, so the user does not need to click the button.
        If e.KeyChar = Convert.ToChar(Keys.Enter) Then

            Call cmd_Aceptar_Click(cmd_Aceptar, System.EventArgs.Empty)

        Else

            'objeto para comprobaciones
            Dim comprobar As New Comprobaciones.Comprobaciones

            ' The typed character is replaced by whatever textoNumerico returns for this box and
            ' decimal count.
            e.KeyChar = comprobar.textoNumerico(e.KeyChar, sender, totalDecimales)

        End If

    End Sub

    Private Sub txtCajaInicial_LostFocus(sender As Object, e As EventArgs) Handles txtCajaInicial.LostFocus

        txtCajaInicial.BackColor = obtencioncolor.ObtenercolorTextBox

    End Sub

    Private Sub cmd_Aceptar_Click(sender As Object, e As EventArgs) Handles cmd_Aceptar.Click

        ' An empty box or text that IsNumeric rejects, such as "abc", takes the else branch. CDbl
        ' then parses using the current culture.
        If txtCajaInicial.Text.Length > 0 AndAlso IsNumeric(txtCajaInicial.Text) Then

            Me.campoSalida = CDbl(txtCajaInicial.Text)

            Me.DialogResult = Windows.Forms.DialogResult.OK

            Me.Close()

        Else

            ' The label text without its colon serves as the warning, with the form title as
            ' caption. Focus then returns so the user can retype.
            MsgBox(Me.Label1.Text.Replace(":", ""), vbInformation, Me.Text)

            Me.txtCajaInicial.Focus()

        End If

    End Sub

    Private Sub txtCajaInicial_TextChanged(sender As Object, e As EventArgs) Handles txtCajaInicial.TextChanged

    End Sub

End Class
