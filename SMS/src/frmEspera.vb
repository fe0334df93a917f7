''' <summary>
''' Shows a waiting form whose timer advances a progress bar by one per tick. At 100, the Fin flag
''' chosen at construction decides whether the form closes or the bar wraps back to 0. Both
''' constructors store the coloring helper, resizing helper and language before calling
''' lanzarPrincipal. That method builds the controls, applies colors, scales the form to the
''' requested size and places it at the given point. Finish lets calling code stop the timer and
''' close the form at any moment.
''' </summary>
Public Class frmEspera
    Dim COL As Redimensionar.Colorear
    Dim TAM As New Redimensionar.Redimensionar
    Dim idioma As String
    Dim Fin As Boolean

    Public Sub New(ByVal con As System.Data.OleDb.OleDbConnection,
                   ByVal posicion As Point, ByVal tamaño As Size, ByVal _col As Redimensionar.Colorear, _tam As Redimensionar.Redimensionar, _idioma As String)
        COL = _col
        TAM = _tam
        idioma = _idioma
        ' Defaulting to True makes this overload close the form after a single pass from 0 to 100.
        Fin = True
        Me.lanzarPrincipal(tamaño, posicion)
    End Sub

    Public Sub New(ByVal con As System.Data.OleDb.OleDbConnection,
                   ByVal posicion As Point, ByVal tamaño As Size, ByVal _col As Redimensionar.Colorear, _tam As Redimensionar.Redimensionar, _idioma As String, ByVal _fin As Boolean)
        COL = _col
        TAM = _tam
        idioma = _idioma
        Fin = _fin
        lanzarPrincipal(tamaño, posicion)
    End Sub

    Public Sub lanzarPrincipal(ByVal tamaño As Size, ByVal posicion As Point)
        InitializeComponent()

        ' COL must already be assigned here, which is why both constructors set the fields before
        ' calling this method.
        COL.ColorearFormulario(Me)
        TAM.CambiarTamaño(Me, Me.Width, Me.Height, tamaño.Width, tamaño.Height)
        Me.Top = posicion.Y
        Me.Left = posicion.X

        Panel1.BackColor = COL.ObtenerColor_Barras

    End Sub

    Private Sub tmrEspera_Tick(sender As Object, e As EventArgs) Handles tmrEspera.Tick

        If progreso.Value = 100 Then

            If Fin = True Then
                tmrEspera.Enabled = False
                Me.Close()
            Else
                ' With Fin False the bar keeps cycling from 0 to 100, so only Finish closes the
                ' form.
                progreso.Value = 0
            End If
        Else
            progreso.Value += 1
        End If
    End Sub

    Friend Sub Finish()
        tmrEspera.Enabled = False
        Me.Close()
    End Sub
End Class
