' A dialog that asks for an amount and returns it in importeBonoDenda with DialogResult OK, or
' closes with Cancel. The constructor stores the connection and path settings, points the shared
' Principal.bd at the connection, and builds the colouring and resizing helpers before creating
' the controls. Callers read importeBonoDenda only after an OK result.
Imports System.Data.OleDb

Public Class frmBonoDenda

    Private cd As ColorearNet
    Dim oConexion As OleDbConnection
    Dim oConexion2 As OleDbConnection
    Dim objRedimensionarNet As RedimensionarNet
    Dim disco As String
    Dim proc As String
    Dim anchoFrm As Double ' ancho del formulario
    Dim altoFrm As Double ' alto del formulaio
    Dim metodoEntrada As String
    Dim directa As String
    Dim nombreBD As String
    Private o_Idioma As IdiomasNet
    Public Sub New(conexion As OleDbConnection, disco As String, proc As String, ByVal idiomaTrad As String, ByVal posicion As Point, ByVal tamañofORM As Size)

        oConexion = conexion
        Me.disco = disco
        Me.proc = proc
        Me.directa = Me.disco + Me.proc
        Me.metodoEntrada = idiomaTrad
        Principal.bd = New ConexionNet(oConexion)
        ' This runs after oConexion is assigned, because obtenerNombreBD reads it.
        Me.nombreBD = obtenerNombreBD()
        Me.objRedimensionarNet = New RedimensionarNet(Me.oConexion, disco, proc)
        ' cd must exist before lanzarPrincipal, which colours the form with it.
        cd = New ColorearNet(Me.oConexion, Me.disco, Me.proc, Reflection.Assembly.GetExecutingAssembly.GetName.Name + "_" + Me.GetType.ToString)
        lanzarPrincipal(tamañofORM, posicion)
        ' Translation runs after lanzarPrincipal so the controls already exist.
        traducir()
    End Sub

    Private Sub traducir()
        ' A metodoEntrada of "1" skips translation.
        If Me.metodoEntrada <> "1" Then
            Me.o_Idioma = New IdiomasNet()
            Me.o_Idioma.TraducirFormulario(Me.oConexion, Me)
        End If
    End Sub

    Public Sub lanzarPrincipal(tamaño As Size, ByVal posicion As Point)
        InitializeComponent()
        cd.ColorearFormulario(Me)
        ' Scales the form and its controls from the designer size to the size passed in.
        Me.objRedimensionarNet.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, False)
        Me.Top = posicion.Y
        Me.Left = posicion.X
    End Sub

    Public Function obtenerNombreBD() As String
        Dim cdbd As String = ""
        ' For example, a DataSource of C:\datos\Tienda.mdb gives "Tienda", which is returned as
        ' "TIENDA".
        cdbd = Split(IO.Path.GetFileName(Me.oConexion.DataSource), ".")(0)

        ' Connection strings with extended properties use the Database name instead of the file
        ' name.
        If (LCase(oConexion.ConnectionString).Contains("extended properties")) Then
            '' es uan conexion excel o extendida
            cdbd = oConexion.Database
        End If
        Return UCase(cdbd)
    End Function

    ''' <summary>
    ''' Stays 0 when the dialog is cancelled.
    ''' </summary>
    Public Property importeBonoDenda As Double = 0

    Private Sub txtImporte_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtImporte.KeyPress
        Dim o_Comprobaciones As Comprobaciones.Comprobaciones = New Comprobaciones.Comprobaciones
        ' The character returned by textoNumerico replaces the typed key.
        e.KeyChar = o_Comprobaciones.textoNumerico(e.KeyChar, sender, 2)

    End Sub


    Private Sub cmdAplicaTRegalo_Click(sender As Object, e As EventArgs) Handles cmdAplicaTRegalo.Click


        Dim importe As Double
        ' Empty or unparsable text keeps the dialog open and refocuses the box.
        If txtImporte.Text.Length > 0 AndAlso Double.TryParse(txtImporte.Text, importe) Then
            Me.importeBonoDenda = importe
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            MsgBox("Inserte un importe", vbInformation, "Denda")
            txtImporte.Focus()
        End If

    End Sub

    Private Sub cmdCancelaTRegalo_Click(sender As Object, e As EventArgs) Handles cmdCancelaTRegalo.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtImporte_GotFocus(sender As Object, e As EventArgs) Handles txtImporte.GotFocus
        txtImporte.BackColor = cd.ObtenerColor_Foco
        ' Selecting all the text lets typing replace the old amount.
        txtImporte.SelectAll()
    End Sub

    Private Sub txtImporte_LostFocus(sender As Object, e As EventArgs) Handles txtImporte.LostFocus
        txtImporte.BackColor = cd.ObtenercolorTextBox
    End Sub
End Class
