' Shows a dialog whose label carries a given number and closes with OK. The constructor stores the
' connection and language and builds the coloring and resizing helpers. It then calls
' lanzarPrincipal, which creates the controls, colors and resizes them, and fills the label.
' Translation runs after that, and the Load handler applies the final colors.
Imports System.Data.OleDb
Public Class frmNoPuedeAnular

    Dim _CON As OleDbConnection
    Dim mycolorear As ColorearNet
    Dim idioma As String = "ES"
    Dim Traducir As IdiomasNet
    Dim redimensionar As RedimensionarNet

    Public Sub New(ByVal _con As OleDbConnection, ByVal disco_num As String, ByVal procesador As String, ByVal _idioma As String, ByVal posicion As Point, ByVal tamaño As Size, ByVal numero As Long)

        Me._CON = _con
        Me.idioma = _idioma
        mycolorear = New ColorearNet(Me._CON, disco_num, procesador, Reflection.Assembly.GetExecutingAssembly.GetName.Name & "." & Me.GetType.ToString)
        redimensionar = New RedimensionarNet(Me._CON, disco_num, procesador)
        ' Must follow the helper creation above, since lanzarPrincipal uses both helpers and is
        ' where InitializeComponent creates the controls.
        lanzarPrincipal(tamaño, posicion, numero)

        'Traducir controles.
        TraducirControles()

    End Sub

    Private Sub TraducirControles()
        ' Forms in "ES" keep their designer text; any other language code triggers translation.
        If idioma <> "ES" Then
            Traducir = New IdiomasNet()
            Call Traducir.TraducirFormulario(Me._CON, Me)
        End If
    End Sub

    Public Sub lanzarPrincipal(ByVal tamaño As Size, ByVal posicion As Point, ByVal numero As Long)
        InitializeComponent()

        mycolorear.ColorearFormulario(Me)

        redimensionar.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height, False)
        ' Replaces every occurrence of the text looked up with key 150268 by the number; the label
        ' is unchanged if that text is absent.
        Me.Label1.Text = Me.Label1.Text.Replace(VB.frmPrincipal.modcontrol.RecuperarValor(150268), CStr(numero))

    End Sub

    Private Sub cmdAceptar_Click(sender As Object, e As EventArgs) Handles cmdAceptar.Click

        ' Lets a caller using ShowDialog see the acceptance.
        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub frmNoPuedeAnular_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Load fires after the constructor, so these colors are applied last.
        Me.BackColor = mycolorear.ObtenerColor_Barras
        Me.Panel1.BackColor = mycolorear.ObtenerColor_Foco
    End Sub
End Class
